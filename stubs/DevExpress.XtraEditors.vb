' Stand-in for DevExpress.XtraEditors (part of the DevExpress WinForms control suite, a vendor
' library not to be had here): panels, buttons, labels, check boxes, toggle switches, link labels,
' list boxes, split containers, progress bars and the repository items that ribbon editors use,
' each on top of the matching System.Windows.Forms control. Plain looks.
Imports System.ComponentModel

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default] = 0
        NoBorder = 1
        Simple = 2
        Flat = 3
        HotFlat = 4
        UltraFlat = 5
        Style3D = 6
        Office2003 = 7
    End Enum

    ''' <summary>Presentazione di immagini; il clic arriva come Click del controllo.</summary>
    Partial Public Class ImageSlider
        Inherits PictureBox

        Public Event ContextButtonClick As DevExpress.Utils.ContextItemClickEventHandler
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    ''' <summary>Bordo dei controlli: nessuno resta nessuno, ogni altro è il bordo semplice di WinForms.</summary>
    Friend Module Bordi
        Friend Function DaWinForms(ByVal bordo As System.Windows.Forms.BorderStyle) As DevExpress.XtraEditors.Controls.BorderStyles
            Return If(bordo = System.Windows.Forms.BorderStyle.None, DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, DevExpress.XtraEditors.Controls.BorderStyles.Default)
        End Function
        Friend Function AWinForms(ByVal bordo As DevExpress.XtraEditors.Controls.BorderStyles) As System.Windows.Forms.BorderStyle
            Return If(bordo = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
        End Function
    End Module

    Partial Public Class PanelControl
        Inherits Panel

        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return Bordi.DaWinForms(MyBase.BorderStyle)
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                MyBase.BorderStyle = Bordi.AWinForms(value)
            End Set
        End Property
    End Class

    ''' <summary>Riquadro con titolo (Text).</summary>
    Partial Public Class GroupControl
        Inherits GroupBox
    End Class

    Partial Public Class SimpleButton
        Inherits Button
    End Class

    Partial Public Class LabelControl
        Inherits Label

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject()

        Public Sub New()
            AddHandler Appearance.Cambiato, Sub() ApplicaAspetto()
        End Sub

        ''' <summary>Colori e carattere scelti; con UseTextOptions, Top porta il testo in alto.</summary>
        Private Sub ApplicaAspetto()
            Appearance.Applica(Me)
            If Appearance.Options.UseTextOptions Then
                Select Case Appearance.TextOptions.VAlignment
                    Case DevExpress.Utils.VertAlignment.Top : TextAlign = ContentAlignment.TopLeft
                    Case DevExpress.Utils.VertAlignment.Bottom : TextAlign = ContentAlignment.BottomLeft
                    Case Else : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End If
        End Sub

        ''' <summary>None: dimensione fissa; gli altri valori adattano l'etichetta al testo.</summary>
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return If(AutoSize, LabelAutoSizeMode.Default, LabelAutoSizeMode.None)
            End Get
            Set(value As LabelAutoSizeMode)
                AutoSize = (value <> LabelAutoSizeMode.None)
            End Set
        End Property
    End Class

    ''' <summary>Casella di spunta; Properties.Caption è il testo.</summary>
    Partial Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As Repository.RepositoryItemCheckEdit

        Public Sub New()
            Properties = New Repository.RepositoryItemCheckEdit(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(If(value, False))
            End Set
        End Property
    End Class

    ''' <summary>Interruttore: IsOn, con Toggled a ogni cambio; il testo segue OnText/OffText.</summary>
    Partial Public Class ToggleSwitch
        Inherits CheckBox

        Public ReadOnly Property Properties As New Repository.RepositoryItemToggleSwitch()

        Public Event Toggled As EventHandler

        Public Sub New()
            Appearance = System.Windows.Forms.Appearance.Button
            AddHandler Properties.Cambiata, Sub() AggiornaTesto()
            AggiornaTesto()
        End Sub

        Public Property IsOn As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            AggiornaTesto()
            RaiseEvent Toggled(Me, EventArgs.Empty)
        End Sub

        Private Sub AggiornaTesto()
            Text = If(Checked, Properties.OnText, Properties.OffText)
        End Sub
    End Class

    ''' <summary>Collegamento web: EditValue è il testo mostrato; il clic apre l'indirizzo.</summary>
    Partial Public Class HyperLinkEdit
        Inherits LinkLabel

        Public ReadOnly Property Properties As New Repository.RepositoryItemHyperLinkEdit()

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = CStr(If(value, ""))
            End Set
        End Property

        Protected Overrides Sub OnLinkClicked(e As LinkLabelLinkClickedEventArgs)
            MyBase.OnLinkClicked(e)
            If Text.Length > 0 Then
                Try
                    Process.Start(Text)
                Catch ex As Exception
                End Try
            End If
        End Sub
    End Class

    Partial Public Class ListBoxControl
        Inherits ListBox

        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return Bordi.DaWinForms(MyBase.BorderStyle)
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                MyBase.BorderStyle = Bordi.AWinForms(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Due pannelli con divisore: SplitterPosition è la distanza del divisore, Horizontal affianca i
    ''' pannelli; ogni spostamento del divisore solleva SplitterPositionChanged.
    ''' </summary>
    Partial Public Class SplitContainerControl
        Inherits SplitContainer

        Public Event SplitterPositionChanged As EventHandler

        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                Dim massimo = If(Orientation = Orientation.Vertical, Width, Height) - Panel2MinSize - SplitterWidth
                SplitterDistance = Math.Max(Panel1MinSize, Math.Min(value, Math.Max(Panel1MinSize, massimo)))
            End Set
        End Property

        Public Property Horizontal As Boolean
            Get
                Return Orientation = Orientation.Vertical
            End Get
            Set(value As Boolean)
                Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        Public Sub New()
            AddHandler SplitterMoved, Sub() RaiseEvent SplitterPositionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Barra di avanzamento: Position è il valore, Properties.Minimum/Maximum i limiti.</summary>
    Partial Public Class ProgressBarControl
        Inherits ProgressBar

        Public ReadOnly Property Properties As New Repository.RepositoryItemProgressBar()

        Public Sub New()
            AddHandler Properties.Cambiata, Sub()
                                                Minimum = Math.Min(Properties.Minimum, Properties.Maximum)
                                                Maximum = Properties.Maximum
                                            End Sub
            Minimum = Properties.Minimum
            Maximum = Properties.Maximum
        End Sub

        ''' <summary>Fuori dai limiti vale il limite più vicino.</summary>
        Public Property Position As Integer
            Get
                Return Value
            End Get
            Set(valore As Integer)
                Value = Math.Max(Minimum, Math.Min(Maximum, valore))
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>Impostazioni di un editor, condivise dal controllo o dalla voce di barra che le usa.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class RepositoryItem
        Inherits Component

        Public Property Name As String = ""
    End Class

    Partial Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)

        Public Sub AddRange(items As RepositoryItem())
            For Each i In items
                Add(i)
            Next
        End Sub
    End Class

    Partial Public Class RepositoryItemDateEdit
        Inherits RepositoryItem
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Limiti di una barra di avanzamento; ogni cambio è notificato alle barre che li usano.</summary>
    Partial Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Implements ISupportInitialize

        Private _Minimum As Integer = 0
        Private _Maximum As Integer = 100
        Friend Event Cambiata As EventHandler

        Public Property Minimum As Integer
            Get
                Return _Minimum
            End Get
            Set(value As Integer)
                _Minimum = value
                RaiseEvent Cambiata(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _Maximum
            End Get
            Set(value As Integer)
                _Maximum = value
                RaiseEvent Cambiata(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Impostazioni della casella di spunta: Caption è il testo della casella.</summary>
    Partial Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Implements ISupportInitialize

        Private ReadOnly _Proprietario As CheckBox

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject()

        Friend Sub New(proprietario As CheckBox)
            _Proprietario = proprietario
            AddHandler Appearance.Cambiato, Sub() Appearance.Applica(_Proprietario)
        End Sub

        Public Property Caption As String
            Get
                Return _Proprietario.Text
            End Get
            Set(value As String)
                _Proprietario.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Partial Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItem
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Testi dell'interruttore acceso e spento.</summary>
    Partial Public Class RepositoryItemToggleSwitch
        Inherits RepositoryItem
        Implements ISupportInitialize

        Private _OnText As String = "On"
        Private _OffText As String = "Off"
        Friend Event Cambiata As EventHandler

        Public Property OnText As String
            Get
                Return _OnText
            End Get
            Set(value As String)
                _OnText = value
                RaiseEvent Cambiata(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property OffText As String
            Get
                Return _OffText
            End Get
            Set(value As String)
                _OffText = value
                RaiseEvent Cambiata(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
