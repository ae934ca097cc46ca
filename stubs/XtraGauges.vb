' Stand-in for the DevExpress XtraGauges controls that Form1 declares (no registry serves them):
' a GaugeControl paints what its gauges hold, plainly: a scale's value as a bar against its range,
' a digital gauge's text, a state indicator's state as a coloured light.
Namespace DevExpress.XtraGauges.Win

    Public Class GaugeControl
        Inherits Control

        Public ReadOnly Property Gauges As New List(Of Gauges.GaugePart)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            For Each gauge As Gauges.GaugePart In Gauges
                gauge.Paint(Me, e.Graphics)
            Next
        End Sub

    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges

    ''' <summary>
    ''' A gauge or one of its parts. Once painted it knows its control, and a change repaints it.
    ''' </summary>
    Public MustInherit Class GaugePart

        Private m_Owner As Control

        ' The parts that a gauge holds, painted with it.
        Friend Overridable Function Parts() As IEnumerable(Of GaugePart)
            Return {}
        End Function

        Friend Overridable Sub Paint(ByVal owner As Control, ByVal g As Graphics)
            m_Owner = owner
            For Each part As GaugePart In Parts()
                part.Paint(owner, g)
            Next
        End Sub

        Protected Sub Changed()
            If m_Owner IsNot Nothing Then m_Owner.Invalidate()
        End Sub

    End Class

    Public MustInherit Class ScaleGauge
        Inherits GaugePart

        Public ReadOnly Property Scales As New List(Of ScaleComponent)

        Friend Overrides Function Parts() As IEnumerable(Of GaugePart)
            Return Scales
        End Function

    End Class

    Public MustInherit Class ScaleComponent
        Inherits GaugePart

        Private m_MinValue As Single
        Private m_MaxValue As Single = 100
        Private m_Value As Single

        Public Property MinValue() As Single
            Get
                Return m_MinValue
            End Get
            Set(ByVal Value As Single)
                m_MinValue = Value
                Changed()
            End Set
        End Property

        Public Property MaxValue() As Single
            Get
                Return m_MaxValue
            End Get
            Set(ByVal Value As Single)
                m_MaxValue = Value
                Changed()
            End Set
        End Property

        Public Property Value() As Single
            Get
                Return m_Value
            End Get
            Set(ByVal Value As Single)
                m_Value = Value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Paint(ByVal owner As Control, ByVal g As Graphics)
            MyBase.Paint(owner, g)
            Dim area As Rectangle = owner.ClientRectangle
            Dim share As Single = 0
            If m_MaxValue > m_MinValue Then share = Math.Max(0, Math.Min(1, (m_Value - m_MinValue) / (m_MaxValue - m_MinValue)))
            g.FillRectangle(Brushes.LightGray, 0, area.Height - 16, area.Width, 16)
            g.FillRectangle(Brushes.SteelBlue, 0, area.Height - 16, CInt(area.Width * share), 16)
            g.DrawString(m_MinValue & " .. " & m_MaxValue & ": " & m_Value, owner.Font, Brushes.Black, 0, 0)
        End Sub

    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Circular

    Public Class CircularGauge
        Inherits ScaleGauge
    End Class

    Public Class ArcScaleComponent
        Inherits ScaleComponent
    End Class

    ''' <summary>
    ''' Unlike a DevExpress background layer, which draws the gauge's face, this class is empty and
    ''' is not a GaugePart, so nothing ever paints it.
    ''' </summary>
    Public Class ArcScaleBackgroundLayerComponent
    End Class

    ''' <summary>
    ''' This class is empty in this stub, so no needle is drawn, unlike DevExpress; the scale's
    ''' value shows only as the bar that ScaleComponent paints.
    ''' </summary>
    Public Class ArcScaleNeedleComponent
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Linear

    Public Class LinearGauge
        Inherits ScaleGauge
    End Class

    Public Class LinearScaleComponent
        Inherits ScaleComponent
    End Class

    Public Class LinearScaleBackgroundLayerComponent
    End Class

    Public Class LinearScaleLevelComponent
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.Digital

    Public Class DigitalGauge
        Inherits GaugePart

        Private m_Text As String = ""

        ''' <summary>
        ''' DigitCount is only kept here; Paint draws the whole text whatever its value, while a
        ''' DevExpress digital gauge shows that many digits.
        ''' </summary>
        Public Property DigitCount As Integer

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                m_Text = Value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Paint(ByVal owner As Control, ByVal g As Graphics)
            MyBase.Paint(owner, g)
            Using digits As New Font(FontFamily.GenericMonospace, owner.Height / 2, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString(m_Text, digits, Brushes.DarkGreen, 2, 2)
            End Using
        End Sub

    End Class

    Public Class DigitalBackgroundLayerComponent
    End Class

End Namespace

Namespace DevExpress.XtraGauges.Win.Gauges.State

    Public Class StateIndicatorGauge
        Inherits GaugePart

        Public ReadOnly Property Indicators As New List(Of StateIndicatorComponent)

        Friend Overrides Function Parts() As IEnumerable(Of GaugePart)
            Return Indicators
        End Function

    End Class

    Public Class StateIndicatorComponent
        Inherits GaugePart

        Public ReadOnly Property StateName As String = ""

        Public Sub SetStateByName(ByVal name As String)
            _StateName = name
            Changed()
        End Sub

        Friend Overrides Sub Paint(ByVal owner As Control, ByVal g As Graphics)
            MyBase.Paint(owner, g)
            Dim light As Brush = Brushes.Gray
            If _StateName = "State2" Then light = Brushes.Red
            If _StateName = "State4" Then light = Brushes.LimeGreen
            g.FillEllipse(light, 2, 2, owner.Height - 4, owner.Height - 4)
        End Sub

    End Class

End Namespace
