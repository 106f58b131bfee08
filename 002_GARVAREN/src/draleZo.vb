<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class draleZo
	Inherits System.Windows.Forms.UserControl

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Anchored, not docked, so its width is set by hand. 106 = 132 (left edge of pnlButtons) - 26
	''' (right edge of checkField). Change it when a strip or the panel changes width.
	''' </summary>
	Friend WithEvents txtTesto As System.Windows.Forms.TextBox
	''' <summary>
	''' Docks left after lblRequired (2 to 5) and lblSeparator (5 to 8), because the control docks
	''' its children in the reverse of their Controls.Add order. It therefore spans 8 to 26, which
	''' is where txtTesto starts. TabStop is off, so tabbing skips it and lands on the text box.
	''' </summary>
	Friend WithEvents checkField As System.Windows.Forms.CheckBox
	''' <summary>
	''' Its buttons dock right in reverse add order: btnButton at 44 (16 wide), btnCalendar at 24,
	''' btnUpDown at 4. A hidden button leaves no gap.
	''' </summary>
	Friend WithEvents pnlButtons As System.Windows.Forms.Panel
	''' <summary>
	''' The buttons have CausesValidation off, so clicking one does not raise validation on the text
	''' box that loses focus.
	''' </summary>
	Friend WithEvents btnButton As System.Windows.Forms.Button
	''' <summary>
	''' Starts hidden and shows image 1 of ImageList1. It docks between btnUpDown and btnButton: 44
	''' - 20 = 24.
	''' </summary>
	Friend WithEvents btnCalendar As System.Windows.Forms.Button
	''' <summary>
	''' Starts hidden and shows image 2 of ImageList1. At x 4 and 20 wide, it leaves 4 pixels free
	''' at the panel's left when all three buttons show: 4 + 20 + 20 + 16 = 60. The panel itself
	''' sits at 132 because the control is 194 wide with a padding of 2: 194 - 2 - 60 = 132.
	''' </summary>
	Friend WithEvents btnUpDown As System.Windows.Forms.Button

	Public CancelOperation As Boolean
	Public SelectWHERE As String

	Private _DebugInCorso As Boolean
	Private _Inizializzazione As Boolean
	Dim _FieldType As opz_TipoCampo
	Private _oldFieldType As opz_TipoCampo

	Dim _defaultValue As opz_DefaultValue
	''' <summary>
	''' One Dim declares both limits as Object, so each can hold a value of any type.
	''' </summary>
	Dim _maxValue, _minValue As Object
	''' <summary>
	''' The value is held as a String whatever _FieldType is.
	''' </summary>
	Dim _value As String
	Dim _autoSelection As Boolean

	''' <summary>
	''' Declared as a Byte, so it ranges from 0 to 255.
	''' </summary>
	Dim _fieldDecimal As Byte
	Dim _fieldFormat As String
	Dim _FieldRemoveBlank As Boolean

	Dim _freeText01 As String
	Dim _freeText02 As String
	Dim _freeText03 As String
	Dim _freeText04 As String
	Dim _freeText05 As String
	Dim _Tooltip As String

	Dim _FunctionKey03_Description As String
	Dim _FunctionKey04_Description As String
	Dim _FunctionKey05_Description As String
	Dim _FunctionKey06_Description As String
	Dim _FunctionKey07_Description As String
	Dim _FunctionKey08_Description As String
	Dim _FunctionKey09_Description As String
	Dim _FunctionKey10_Description As String
	Dim _FunctionKey11_Description As String
	Dim _FunctionKey12_Description As String

	Dim _sqlFilter As Boolean

	Dim _buttonKeyCode As opz_TastiFunzione
	Dim _buttonManager As opz_TastiFunzione
	Dim _checkKeyCode As opz_TastiFunzione

	Dim _ExecuteButton As opz_TastiFunzione
	Dim _ExecuteDescription As String
	Dim _ExecuteCommand As String
	Dim _colorScheme As opz_ColorScheme

	Private _hasChanged As Boolean
	Private _EventTextChangedNotSend As Boolean
	Private _EventChangedNotSend As Boolean
	Dim _hasChanged_Control As opz_ChangedValue

	Dim _ReadOnly As Boolean

	Dim _BackColor As System.Drawing.Color
	Dim _foreColor As System.Drawing.Color
	Dim _OriginalBackColor As System.Drawing.Color
	Dim _DisabledBackColor As System.Drawing.Color
	Dim _selBackColor As System.Drawing.Color
	Dim _selForeColor As System.Drawing.Color
	Dim _changingColor As Boolean

	Dim _CheckBox As Boolean
	Dim _ShowButton As Boolean
	Dim _ShowCalendarButton As Boolean
	Dim _ShowSpinButton As Boolean
	Dim _ScrollBars As Integer
	Dim _Alignment As Integer
	Dim _ButtonCaption As String
	Dim _ButtonPicture As System.Drawing.Image
	Private _Check_Value As Boolean
	Dim _Enabled As Boolean
	Dim _HideButton As Boolean

	Dim _MaxLength As Integer
	Dim _MultiLine As Boolean
	''' <summary>
	''' Kept as a String, not a Char.
	''' </summary>
	Private _PasswordChar As String
	Dim _Height As Integer

	Dim _BorderColor As System.Drawing.Color
	Dim _BorderColor_Error As System.Drawing.Color
	Dim _BorderStyle As System.Windows.Forms.BorderStyle
	Private _HasFocus As Boolean
	Private _Rettangolo As System.Drawing.Rectangle
	Private _ErrorCheck As Boolean
	Private _ResultFont As System.Drawing.Font

	Private _Font As System.Drawing.Font
	Private _SaveContent As Boolean
	Private _text As String

	Dim _onFocus As Boolean

	Dim _SelectText As Boolean

	Dim _RequiredField As Boolean
	Dim _RequiredField_Status As Boolean
	Dim _RequiredField_ColorOK As System.Drawing.Color
	Dim _RequiredField_ColorKO As System.Drawing.Color

	Dim _Label_Oggetto As System.Windows.Forms.Control
	Dim _Label_text As String
	Dim _Label_FormattazioneAutomatica As Boolean
	Dim _Label_StileFormattazione As opz_StileFormattazione

	Dim _ClasseDati As Object
	''' <summary>
	''' Both result fields are plain Strings, separate from _value, so the text shown and the label
	''' text can differ from the stored value.
	''' </summary>
	Dim _classeDati_RisultatoCampo As String		'Variace parlante con il testo contenuto nella casella di testo
	Dim _classeDati_RisultatoLabel As String

	''' <summary>
	''' _ClasseDati_Automatismi and _ClasseDati_ErroreCampo are Booleans, so both start False until
	''' set.
	''' </summary>
	Dim _ClasseDati_Automatismi As Boolean
	Dim _ClasseDati_ErroreCampo As Boolean

	Dim _TextAlign As opz_Alignment
	Dim _TextShowing As Boolean
	Dim _TextChanging As Boolean

#Region "VARIABILI UTILIZZATE PER PERMETTERE IL DEBUG SOTTO LE VARIE FORME POSSIBILI"

	' VALORE/VARIABILE PER LA DEFINIZIONE DEL VALORE DEL CONTROLLO PASSATO AL BUSINESS OBJECT
	Private Const _HiddenDateValue As String = "01/01/1900"

#End Region

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally lets the base class dispose even if a component throws.
        Try
            ' Only on an explicit Dispose, not from the finalizer. This also disposes ImageList1,
            ' which was created inside this container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(draleZo))
        Me.txtTesto = New System.Windows.Forms.TextBox()
        Me.checkField = New System.Windows.Forms.CheckBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnUpDown = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCalendar = New System.Windows.Forms.Button()
        Me.btnButton = New System.Windows.Forms.Button()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTesto
        '
        Me.txtTesto.AcceptsReturn = True
        Me.txtTesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtTesto.BackColor = System.Drawing.Color.White
        Me.txtTesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTesto.Location = New System.Drawing.Point(26, 4)
        Me.txtTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.Size = New System.Drawing.Size(106, 13)
        Me.txtTesto.TabIndex = 0
        '
        'checkField
        '
        Me.checkField.BackColor = System.Drawing.Color.Transparent
        Me.checkField.Dock = System.Windows.Forms.DockStyle.Left
        Me.checkField.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkField.Location = New System.Drawing.Point(8, 2)
        Me.checkField.Margin = New System.Windows.Forms.Padding(0)
        Me.checkField.Name = "checkField"
        Me.checkField.Padding = New System.Windows.Forms.Padding(2, 1, 0, 1)
        Me.checkField.Size = New System.Drawing.Size(18, 17)
        Me.checkField.TabIndex = 2
        Me.checkField.TabStop = False
        Me.checkField.UseVisualStyleBackColor = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnUpDown)
        Me.pnlButtons.Controls.Add(Me.btnCalendar)
        Me.pnlButtons.Controls.Add(Me.btnButton)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButtons.Location = New System.Drawing.Point(132, 2)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(60, 17)
        Me.pnlButtons.TabIndex = 5
        '
        'btnUpDown
        '
        Me.btnUpDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUpDown.CausesValidation = False
        Me.btnUpDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUpDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnUpDown.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnUpDown.FlatAppearance.BorderSize = 0
        Me.btnUpDown.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUpDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpDown.ImageIndex = 2
        Me.btnUpDown.ImageList = Me.ImageList1
        Me.btnUpDown.Location = New System.Drawing.Point(4, 0)
        Me.btnUpDown.Name = "btnUpDown"
        Me.btnUpDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUpDown.Size = New System.Drawing.Size(20, 17)
        Me.btnUpDown.TabIndex = 12
        Me.btnUpDown.TabStop = False
        Me.btnUpDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUpDown.UseVisualStyleBackColor = False
        Me.btnUpDown.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "16_search")
        Me.ImageList1.Images.SetKeyName(1, "16_Calendar")
        Me.ImageList1.Images.SetKeyName(2, "spinButton.png")
        Me.ImageList1.Images.SetKeyName(3, "EmptySpaceItem.png")
        '
        'btnCalendar
        '
        Me.btnCalendar.BackColor = System.Drawing.Color.Transparent
        Me.btnCalendar.CausesValidation = False
        Me.btnCalendar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCalendar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCalendar.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnCalendar.FlatAppearance.BorderSize = 0
        Me.btnCalendar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCalendar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCalendar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalendar.ImageIndex = 1
        Me.btnCalendar.ImageList = Me.ImageList1
        Me.btnCalendar.Location = New System.Drawing.Point(24, 0)
        Me.btnCalendar.Name = "btnCalendar"
        Me.btnCalendar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCalendar.Size = New System.Drawing.Size(20, 17)
        Me.btnCalendar.TabIndex = 11
        Me.btnCalendar.TabStop = False
        Me.btnCalendar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCalendar.UseVisualStyleBackColor = False
        Me.btnCalendar.Visible = False
        '
        'btnButton
        '
        Me.btnButton.BackColor = System.Drawing.Color.Transparent
        Me.btnButton.CausesValidation = False
        Me.btnButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnButton.FlatAppearance.BorderSize = 0
        Me.btnButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnButton.ImageIndex = 0
        Me.btnButton.ImageList = Me.ImageList1
        Me.btnButton.Location = New System.Drawing.Point(44, 0)
        Me.btnButton.Margin = New System.Windows.Forms.Padding(0)
        Me.btnButton.Name = "btnButton"
        Me.btnButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnButton.Size = New System.Drawing.Size(16, 17)
        Me.btnButton.TabIndex = 9
        Me.btnButton.TabStop = False
        Me.btnButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnButton.UseCompatibleTextRendering = True
        Me.btnButton.UseMnemonic = False
        Me.btnButton.UseVisualStyleBackColor = True
        '
        'lblRequired
        '
        Me.lblRequired.BackColor = System.Drawing.Color.Red
        Me.lblRequired.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRequired.Location = New System.Drawing.Point(2, 2)
        Me.lblRequired.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(3, 17)
        Me.lblRequired.TabIndex = 6
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRequired.UseCompatibleTextRendering = True
        '
        'lblSeparator
        '
        Me.lblSeparator.BackColor = System.Drawing.Color.Transparent
        Me.lblSeparator.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSeparator.Location = New System.Drawing.Point(5, 2)
        Me.lblSeparator.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(3, 17)
        Me.lblSeparator.TabIndex = 7
        Me.lblSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSeparator.UseCompatibleTextRendering = True
        '
        'draleZo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtTesto)
        Me.Controls.Add(Me.checkField)
        Me.Controls.Add(Me.lblSeparator)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblRequired)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.Name = "draleZo"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(194, 21)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
