' Stand-in for DevExpress.Utils and DevExpress.LookAndFeel (part of the DevExpress WinForms control
' suite, a vendor library not to be had here): the shared enums, the context-button event data,
' and the look-and-feel and workspace components, which keep the program's plain look.
Imports System.ComponentModel

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Delegate Sub ContextItemClickEventHandler(sender As Object, e As ContextItemClickEventArgs)

    Partial Public Class ContextItemClickEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Gestore delle disposizioni delle finestre: il programma non ne salva.</summary>
    <DesignTimeVisible(False)>
    Partial Public Class WorkspaceManager
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    ''' <summary>Aspetto predefinito dei controlli: resta quello di sistema.</summary>
    <DesignTimeVisible(False)>
    Partial Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils
    ''' <summary>
    ''' Aspetto di un elemento: colori, carattere e allineamento del testo; Options dice quali valori
    ''' usare. Ogni modifica è notificata al controllo che lo applica.
    ''' </summary>
    Partial Public Class AppearanceObject
        Private _BackColor As Color = Color.Empty
        Private _BackColor2 As Color = Color.Empty
        Private _ForeColor As Color = Color.Empty
        Private _Font As Font

        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()
        Friend Event Cambiato As EventHandler

        Public Sub New()
            AddHandler Options.Cambiato, Sub() RaiseEvent Cambiato(Me, EventArgs.Empty)
            AddHandler TextOptions.Cambiato, Sub() RaiseEvent Cambiato(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return _BackColor
            End Get
            Set(value As Color)
                _BackColor = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return _BackColor2
            End Get
            Set(value As Color)
                _BackColor2 = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _ForeColor
            End Get
            Set(value As Color)
                _ForeColor = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _Font
            End Get
            Set(value As Font)
                _Font = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Applica al controllo i valori che Options dice di usare.</summary>
        Friend Sub Applica(controllo As Control)
            If Options.UseBackColor AndAlso Not _BackColor.IsEmpty Then controllo.BackColor = _BackColor
            If Options.UseForeColor AndAlso Not _ForeColor.IsEmpty Then controllo.ForeColor = _ForeColor
            If Options.UseFont AndAlso _Font IsNot Nothing Then controllo.Font = _Font
        End Sub
    End Class

    Partial Public Class AppearanceOptions
        Private _UseBackColor, _UseForeColor, _UseFont, _UseTextOptions As Boolean
        Friend Event Cambiato As EventHandler

        Public Property UseBackColor As Boolean
            Get
                Return _UseBackColor
            End Get
            Set(value As Boolean)
                _UseBackColor = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property UseForeColor As Boolean
            Get
                Return _UseForeColor
            End Get
            Set(value As Boolean)
                _UseForeColor = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property UseFont As Boolean
            Get
                Return _UseFont
            End Get
            Set(value As Boolean)
                _UseFont = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property UseTextOptions As Boolean
            Get
                Return _UseTextOptions
            End Get
            Set(value As Boolean)
                _UseTextOptions = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Partial Public Class TextOptions
        Private _VAlignment As VertAlignment = VertAlignment.Default
        Friend Event Cambiato As EventHandler

        Public Property VAlignment As VertAlignment
            Get
                Return _VAlignment
            End Get
            Set(value As VertAlignment)
                _VAlignment = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property
    End Class
End Namespace
