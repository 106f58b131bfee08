' Stand-in for DevExpress.XtraGauges (part of the DevExpress WinForms control suite, a vendor library
' not to be had here): a circular gauge drawn plainly with System.Drawing (an arc, a needle at the
' scale's value and the value as text).
Imports System.ComponentModel

Namespace DevExpress.XtraGauges.Base
    ''' <summary>Indicatore che un GaugeControl può mostrare.</summary>
    Public Interface IGauge
    End Interface
End Namespace

Namespace DevExpress.XtraGauges.Win
    ''' <summary>Contenitore degli indicatori: disegna ogni indicatore circolare e si ridisegna a ogni cambio di valore.</summary>
    Partial Public Class GaugeControl
        Inherits System.Windows.Forms.Control

        Public ReadOnly Property Gauges As New GaugeCollection()

        Public Sub New()
            DoubleBuffered = True
            AddHandler Gauges.Cambiata, Sub() Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For Each g In Gauges.OfType(Of Gauges.Circular.CircularGauge)()
                g.Disegna(e.Graphics, ClientRectangle, Font, ForeColor)
            Next
        End Sub
    End Class

    Partial Public Class GaugeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Base.IGauge)

        Friend Event Cambiata As EventHandler

        Public Sub AddRange(gauges As Base.IGauge())
            For Each g In gauges
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Base.IGauge)
            MyBase.InsertItem(index, item)
            If TypeOf item Is Gauges.Circular.CircularGauge Then AddHandler DirectCast(item, Gauges.Circular.CircularGauge).Cambiato, Sub() RaiseEvent Cambiata(Me, EventArgs.Empty)
            RaiseEvent Cambiata(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Circular
    ''' <summary>Indicatore circolare: la prima scala dà arco, lancetta e valore.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class CircularGauge
        Inherits Component
        Implements Base.IGauge

        Public Property Name As String = ""
        Public ReadOnly Property Scales As New ComponentList(Of ArcScaleComponent)()
        Public ReadOnly Property Needles As New ComponentList(Of ArcScaleNeedleComponent)()
        Public ReadOnly Property BackgroundLayers As New ComponentList(Of ArcScaleBackgroundLayerComponent)()
        Friend Event Cambiato As EventHandler

        Public Sub New()
            AddHandler Scales.Aggiunto, Sub(s) AddHandler s.Cambiato, Sub() RaiseEvent Cambiato(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Arco di 270 gradi da sinistra in basso; la lancetta segna la posizione del valore fra MinValue e MaxValue.</summary>
        Friend Sub Disegna(g As Graphics, area As Rectangle, carattere As Font, colore As Color)
            If Scales.Count = 0 Then Return
            Dim scala = Scales(0)
            Dim lato = Math.Min(area.Width, area.Height) - 8
            If lato <= 0 Then Return
            Dim cerchio As New Rectangle(area.X + (area.Width - lato) \ 2, area.Y + (area.Height - lato) \ 2, lato, lato)
            Using penna As New Pen(colore, 3)
                g.DrawArc(penna, cerchio, 135, 270)
            End Using
            Dim ampiezza = scala.MaxValue - scala.MinValue
            Dim frazione = If(ampiezza = 0, 0, (Math.Max(scala.MinValue, Math.Min(scala.MaxValue, scala.Value)) - scala.MinValue) / ampiezza)
            Dim angolo = (135 + 270 * frazione) * Math.PI / 180
            Dim centro As New PointF(cerchio.X + lato / 2.0F, cerchio.Y + lato / 2.0F)
            Dim punta As New PointF(CSng(centro.X + Math.Cos(angolo) * lato * 0.4), CSng(centro.Y + Math.Sin(angolo) * lato * 0.4))
            If Needles.Count > 0 Then
                Using penna As New Pen(Color.Red, 2)
                    g.DrawLine(penna, centro, punta)
                End Using
            End If
            Using pennello As New SolidBrush(colore)
                Dim testo = scala.Value.ToString("0")
                Dim misura = g.MeasureString(testo, carattere)
                g.DrawString(testo, carattere, pennello, centro.X - misura.Width / 2, cerchio.Bottom - misura.Height - lato * 0.1F)
            End Using
        End Sub
    End Class

    Partial Public Class ComponentList(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Friend Event Aggiunto As Action(Of T)

        Public Sub AddRange(items As T())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            RaiseEvent Aggiunto(item)
        End Sub
    End Class

    ''' <summary>Scala: valore fra MinValue e MaxValue; ogni cambio ridisegna l'indicatore.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class ArcScaleComponent
        Inherits Component

        Private _MinValue As Single = 0
        Private _MaxValue As Single = 100
        Private _Value As Single = 0
        Friend Event Cambiato As EventHandler

        Public Property Name As String = ""

        Public Property MinValue As Single
            Get
                Return _MinValue
            End Get
            Set(value As Single)
                _MinValue = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property MaxValue As Single
            Get
                Return _MaxValue
            End Get
            Set(value As Single)
                _MaxValue = value
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Value As Single
            Get
                Return _Value
            End Get
            Set(valore As Single)
                _Value = valore
                RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>Lancetta della scala ArcScale.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class ArcScaleNeedleComponent
        Inherits Component

        Public Property Name As String = ""
        Public Property ArcScale As ArcScaleComponent
    End Class

    ''' <summary>Sfondo della scala ArcScale.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class ArcScaleBackgroundLayerComponent
        Inherits Component

        Public Property Name As String = ""
        Public Property ArcScale As ArcScaleComponent
    End Class
End Namespace
